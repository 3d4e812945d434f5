<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HelpView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HelpView))
        Me.WebView = New DOMView2.DOMView()
        Me.EditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblLaunch = New System.Windows.Forms.Label()
        Me.EditMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebView
        '
        Me.WebView.AutoFillEnabled = False
        Me.WebView.BackColor = System.Drawing.Color.White
        Me.WebView.ContextMenuStrip = Me.EditMenu
        Me.WebView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView.Location = New System.Drawing.Point(0, 0)
        Me.WebView.Name = "WebView"
        Me.WebView.SearchUrl = "https://google.co.uk/search?q={0}"
        Me.WebView.Size = New System.Drawing.Size(844, 561)
        Me.WebView.TabIndex = 0
        Me.WebView.Text = "WebView1"
        '
        'EditMenu
        '
        Me.EditMenu.BackColor = System.Drawing.Color.White
        Me.EditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyMenu, Me.ToolStripSeparator9, Me.RefreshMenu})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(120, 62)
        '
        'CopyMenu
        '
        Me.CopyMenu.Image = My.Resources.Resources.copy
        Me.CopyMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyMenu.Name = "CopyMenu"
        Me.CopyMenu.Size = New System.Drawing.Size(119, 26)
        Me.CopyMenu.Text = "Copy"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(116, 6)
        '
        'RefreshMenu
        '
        Me.RefreshMenu.Image = My.Resources.Resources.refresh_20
        Me.RefreshMenu.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RefreshMenu.Name = "RefreshMenu"
        Me.RefreshMenu.Size = New System.Drawing.Size(119, 26)
        Me.RefreshMenu.Text = "Refresh"
        '
        'LblLaunch
        '
        Me.LblLaunch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblLaunch.BackColor = System.Drawing.Color.Gainsboro
        Me.LblLaunch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblLaunch.Image = CType(resources.GetObject("LblLaunch.Image"), System.Drawing.Image)
        Me.LblLaunch.Location = New System.Drawing.Point(808, 9)
        Me.LblLaunch.Name = "LblLaunch"
        Me.LblLaunch.Size = New System.Drawing.Size(24, 24)
        Me.LblLaunch.TabIndex = 1
        '
        'HelpViewFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(844, 561)
        Me.Controls.Add(Me.LblLaunch)
        Me.Controls.Add(Me.WebView)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HelpViewFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Help Viewer"
        Me.EditMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebView As DOMView2.DOMView
    Friend WithEvents EditMenu As ContextMenuStrip
    Friend WithEvents CopyMenu As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents RefreshMenu As ToolStripMenuItem
    Friend WithEvents LblLaunch As System.Windows.Forms.Label
End Class
