<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WebForm
    Inherits GarteFen.PackingPartnerV3.HelpForm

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WebForm))
        Me.WebView = New DOMView2.DOMView()
        Me.NavStrip = New DOMView2.DVAddressBar()
        Me.UrlMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UrlCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.OpenUrlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenDefMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.spOpen = New System.Windows.Forms.ToolStripSeparator()
        Me.BackMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForwardMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyPageMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyUrlMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.UrlMenu.SuspendLayout()
        Me.EditMenu.SuspendLayout()
        Me.ContMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebView
        '
        Me.WebView.AllowFetch = True
        Me.WebView.AllowFonts = True
        Me.WebView.AllowImages = True
        Me.WebView.AllowMedia = True
        Me.WebView.AllowScript = True
        Me.WebView.AllowStyles = True
        Me.WebView.AreDevToolsEnabled = True
        Me.WebView.AutoFillEditText = ""
        Me.WebView.AutoFillEnabled = True
        Me.WebView.BackColor = System.Drawing.Color.White
        Me.WebView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WebView.IsGeneralAutofillEnabled = False
        Me.WebView.IsMuted = False
        Me.WebView.IsPasswordAutosaveEnabled = False
        Me.WebView.IsStatusBarEnabled = False
        Me.WebView.Location = New System.Drawing.Point(0, 40)
        Me.WebView.Name = "WebView"
        Me.WebView.ScriptDialogsEnabled = True
        Me.WebView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.WebView.Size = New System.Drawing.Size(884, 521)
        Me.WebView.TabIndex = 1
        Me.WebView.Text = "WebView1"
        Me.WebView.UserAgent = Nothing
        Me.WebView.ZoomFactor = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NavStrip
        '
        Me.NavStrip.AddressEnabled = True
        Me.NavStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NavStrip.Browser = Me.WebView
        Me.NavStrip.CanOverflow = False
        Me.NavStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NavStrip.GripMargin = New System.Windows.Forms.Padding(0)
        Me.NavStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.NavStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.NavStrip.Location = New System.Drawing.Point(0, 0)
        Me.NavStrip.Name = "NavStrip"
        Me.NavStrip.Padding = New System.Windows.Forms.Padding(0)
        Me.NavStrip.ShowSearchSuggestions = False
        Me.NavStrip.ShowVisitedSuggestions = True
        Me.NavStrip.Size = New System.Drawing.Size(884, 40)
        Me.NavStrip.Stretch = True
        Me.NavStrip.TabIndex = 0
        Me.NavStrip.UrlContextMenuStrip = Me.UrlMenu
        '
        'UrlMenu
        '
        Me.UrlMenu.BackColor = System.Drawing.Color.White
        Me.UrlMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UrlCut, Me.UrlCopy, Me.UrlPaste})
        Me.UrlMenu.Name = "EditMenu"
        Me.UrlMenu.Size = New System.Drawing.Size(107, 82)
        '
        'UrlCut
        '
        Me.UrlCut.Image = My.Resources.Resources.cut
        Me.UrlCut.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UrlCut.Name = "UrlCut"
        Me.UrlCut.Size = New System.Drawing.Size(106, 26)
        Me.UrlCut.Text = "Cut"
        '
        'UrlCopy
        '
        Me.UrlCopy.Image = My.Resources.Resources.copy
        Me.UrlCopy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UrlCopy.Name = "UrlCopy"
        Me.UrlCopy.Size = New System.Drawing.Size(106, 26)
        Me.UrlCopy.Text = "Copy"
        '
        'UrlPaste
        '
        Me.UrlPaste.Image = My.Resources.Resources.paste
        Me.UrlPaste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UrlPaste.Name = "UrlPaste"
        Me.UrlPaste.Size = New System.Drawing.Size(106, 26)
        Me.UrlPaste.Text = "Paste"
        '
        'EditMenu
        '
        Me.EditMenu.BackColor = System.Drawing.Color.White
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutMenu, Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator9, Me.SelectAllMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(127, 114)
        '
        'CutMenu
        '
        Me.CutMenu.Image = My.Resources.Resources.cut
        Me.CutMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(126, 26)
        Me.CutMenu.Text = "Cut"
        '
        'CopyMenu
        '
        Me.CopyMenu.Image = My.Resources.Resources.copy
        Me.CopyMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(126, 26)
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Image = My.Resources.Resources.paste
        Me.PasteMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.Size = New System.Drawing.Size(126, 26)
        Me.PasteMenu.Text = "Paste"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(123, 6)
        '
        'SelectAllMenu
        '
        Me.SelectAllMenu.Image = CType(resources.GetObject("SelectAllMenu.Image"), System.Drawing.Image)
        Me.SelectAllMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectAllMenu.Name = "SelectAllMenu"
        Me.SelectAllMenu.Size = New System.Drawing.Size(126, 26)
        Me.SelectAllMenu.Text = "Select All"
        '
        'ContMenu
        '
        Me.ContMenu.BackColor = System.Drawing.Color.White
        Me.ContMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenUrlMenu, Me.OpenDefMenu, Me.spOpen, Me.BackMenu, Me.ForwardMenu, Me.RefreshMenu, Me.ToolStripSeparator8, Me.SelectPageMenu, Me.CopyPageMenu, Me.CopyUrlMenu})
        Me.ContMenu.Name = "EditMenu"
        Me.ContMenu.Size = New System.Drawing.Size(159, 224)
        '
        'OpenUrlMenu
        '
        Me.OpenUrlMenu.BackColor = System.Drawing.Color.White
        Me.OpenUrlMenu.Image = My.Resources.Resources.launch
        Me.OpenUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenUrlMenu.Name = "OpenUrlMenu"
        Me.OpenUrlMenu.ShowShortcutKeys = False
        Me.OpenUrlMenu.Size = New System.Drawing.Size(158, 26)
        Me.OpenUrlMenu.Text = "Open"
        '
        'OpenDefMenu
        '
        Me.OpenDefMenu.BackColor = System.Drawing.Color.White
        Me.OpenDefMenu.Image = My.Resources.Resources.webpage
        Me.OpenDefMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenDefMenu.Name = "OpenDefMenu"
        Me.OpenDefMenu.ShowShortcutKeys = False
        Me.OpenDefMenu.Size = New System.Drawing.Size(158, 26)
        Me.OpenDefMenu.Text = "Open in browser"
        '
        'spOpen
        '
        Me.spOpen.BackColor = System.Drawing.Color.White
        Me.spOpen.Name = "spOpen"
        Me.spOpen.Size = New System.Drawing.Size(155, 6)
        '
        'BackMenu
        '
        Me.BackMenu.BackColor = System.Drawing.Color.White
        Me.BackMenu.Image = CType(resources.GetObject("BackMenu.Image"), System.Drawing.Image)
        Me.BackMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BackMenu.Name = "BackMenu"
        Me.BackMenu.ShowShortcutKeys = False
        Me.BackMenu.Size = New System.Drawing.Size(158, 26)
        Me.BackMenu.Text = "Back"
        '
        'ForwardMenu
        '
        Me.ForwardMenu.BackColor = System.Drawing.Color.White
        Me.ForwardMenu.Image = CType(resources.GetObject("ForwardMenu.Image"), System.Drawing.Image)
        Me.ForwardMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ForwardMenu.Name = "ForwardMenu"
        Me.ForwardMenu.ShowShortcutKeys = False
        Me.ForwardMenu.Size = New System.Drawing.Size(158, 26)
        Me.ForwardMenu.Text = "Forward"
        '
        'RefreshMenu
        '
        Me.RefreshMenu.BackColor = System.Drawing.Color.White
        Me.RefreshMenu.Image = CType(resources.GetObject("RefreshMenu.Image"), System.Drawing.Image)
        Me.RefreshMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RefreshMenu.Name = "RefreshMenu"
        Me.RefreshMenu.ShowShortcutKeys = False
        Me.RefreshMenu.Size = New System.Drawing.Size(158, 26)
        Me.RefreshMenu.Text = "Refresh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(155, 6)
        '
        'SelectPageMenu
        '
        Me.SelectPageMenu.BackColor = System.Drawing.Color.White
        Me.SelectPageMenu.Image = CType(resources.GetObject("SelectPageMenu.Image"), System.Drawing.Image)
        Me.SelectPageMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectPageMenu.Name = "SelectPageMenu"
        Me.SelectPageMenu.ShowShortcutKeys = False
        Me.SelectPageMenu.Size = New System.Drawing.Size(158, 26)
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
        Me.CopyPageMenu.Size = New System.Drawing.Size(158, 26)
        Me.CopyPageMenu.Text = "Copy"
        '
        'CopyUrlMenu
        '
        Me.CopyUrlMenu.BackColor = System.Drawing.Color.White
        Me.CopyUrlMenu.Image = CType(resources.GetObject("CopyUrlMenu.Image"), System.Drawing.Image)
        Me.CopyUrlMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyUrlMenu.Name = "CopyUrlMenu"
        Me.CopyUrlMenu.ShowShortcutKeys = False
        Me.CopyUrlMenu.Size = New System.Drawing.Size(158, 26)
        Me.CopyUrlMenu.Text = "Copy Shortcut"
        '
        'WebForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.WebView)
        Me.Controls.Add(Me.NavStrip)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "WebForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Browser window"
        Me.UrlMenu.ResumeLayout(False)
        Me.EditMenu.ResumeLayout(False)
        Me.ContMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NavStrip As DOMView2.DVAddressBar
    Friend WithEvents WebView As DOMView2.DOMView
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
    Friend WithEvents OpenUrlMenu As ToolStripMenuItem
    Friend WithEvents OpenDefMenu As ToolStripMenuItem
    Friend WithEvents spOpen As ToolStripSeparator
    Friend WithEvents UrlMenu As ContextMenuStrip
    Friend WithEvents UrlCut As ToolStripMenuItem
    Friend WithEvents UrlCopy As ToolStripMenuItem
    Friend WithEvents UrlPaste As ToolStripMenuItem
End Class
