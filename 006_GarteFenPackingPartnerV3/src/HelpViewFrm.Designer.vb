<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HelpViewFrm
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpViewFrm))
        Me.CefView = New CSBrowser.DOMView()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CutMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'CefView
        '
        Me.CefView.AddClickListener = False
        Me.CefView.AddDblClickListener = False
        Me.CefView.AddMouseDownListener = False
        Me.CefView.AddMouseUpListener = False
        Me.CefView.AutoFillEnabled = False
        Me.CefView.BackColor = System.Drawing.Color.White
        Me.CefView.ContentStatus = CSBrowser.Enums.PageContentStatus.UNDEFINED
        Me.CefView.ContextMenuStrip = Me.EditMenu
        Me.CefView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CefView.DownloadBar = Nothing
        Me.CefView.FramesEnabled = True
        Me.CefView.ImagesEnabled = True
        Me.CefView.Location = New System.Drawing.Point(0, 0)
        Me.CefView.Name = "CefView"
        Me.CefView.NewTabUrl = "https://google.co.uk"
        Me.CefView.ScriptEnabled = True
        Me.CefView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.CefView.Size = New System.Drawing.Size(844, 561)
        Me.CefView.TabIndex = 0
        Me.CefView.Text = "CefView1"
        '
        'EditMenu
        '
        Me.EditMenu.BackColor = System.Drawing.Color.White
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutMenu, Me.CopyMenu, Me.PasteMenu, Me.ToolStripSeparator9, Me.SelectAllMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(120, 114)
        '
        'CutMenu
        '
        Me.CutMenu.Image = My.Resources.Resources.cut
        Me.CutMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutMenu.Name = "CutMenu"
        Me.CutMenu.Size = New System.Drawing.Size(119, 26)
        Me.CutMenu.Text = "Cut"
        '
        'CopyMenu
        '
        Me.CopyMenu.Image = My.Resources.Resources.copy
        Me.CopyMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(119, 26)
        Me.CopyMenu.Text = "Copy"
        '
        'PasteMenu
        '
        Me.PasteMenu.Image = My.Resources.Resources.paste
        Me.PasteMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteMenu.Name = "PasteMenu"
        Me.PasteMenu.Size = New System.Drawing.Size(119, 26)
        Me.PasteMenu.Text = "Paste"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(116, 6)
        '
        'SelectAllMenu
        '
        Me.SelectAllMenu.Image = CType(resources.GetObject("SelectAllMenu.Image"), System.Drawing.Image)
        Me.SelectAllMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectAllMenu.Name = "SelectAllMenu"
        Me.SelectAllMenu.Size = New System.Drawing.Size(119, 26)
        Me.SelectAllMenu.Text = "Refresh"
        '
        'HelpViewFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(844, 561)
        Me.Controls.Add(Me.CefView)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HelpViewFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Help Viewer"
        Me.EditMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CefView As CSBrowser.DOMView
    Friend WithEvents EditMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CutMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectAllMenu As System.Windows.Forms.ToolStripMenuItem

End Class
