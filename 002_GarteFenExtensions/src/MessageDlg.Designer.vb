<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageDlg
    Inherits GarteFen.HelpViewer.HForm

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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessageDlg))
		Me.cmContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.lbInfo = New System.Windows.Forms.Label()
		Me.lbTop = New System.Windows.Forms.Label()
		Me.llHelp = New System.Windows.Forms.LinkLabel()
		Me.pnButtons = New System.Windows.Forms.StatusStrip()
		Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.Button1 = New System.Windows.Forms.ToolStripDropDownButton()
		Me.Button2 = New System.Windows.Forms.ToolStripDropDownButton()
		Me.Button3 = New System.Windows.Forms.ToolStripDropDownButton()
		Me.Button4 = New System.Windows.Forms.ToolStripDropDownButton()
		Me.wbDetails = New System.Windows.Forms.WebBrowser()
		Me.LblCaption = New System.Windows.Forms.Label()
		Me.chAction = New System.Windows.Forms.CheckBox()
		Me.cmContext.SuspendLayout()
		Me.pnButtons.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmContext
		'
		Me.cmContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
		Me.cmContext.Name = "cmContext"
		Me.cmContext.Size = New System.Drawing.Size(104, 26)
		'
		'CopyToolStripMenuItem
		'
		Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
		Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
		Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
		Me.CopyToolStripMenuItem.Text = "Copy"
		'
		'lbInfo
		'
		Me.lbInfo.AutoSize = True
		Me.lbInfo.BackColor = System.Drawing.Color.WhiteSmoke
		Me.lbInfo.Dock = System.Windows.Forms.DockStyle.Top
		Me.lbInfo.Location = New System.Drawing.Point(0, 48)
		Me.lbInfo.Name = "lbInfo"
		Me.lbInfo.Padding = New System.Windows.Forms.Padding(52, 5, 5, 5)
		Me.lbInfo.Size = New System.Drawing.Size(57, 26)
		Me.lbInfo.TabIndex = 2
		Me.lbInfo.UseMnemonic = False
		'
		'lbTop
		'
		Me.lbTop.BackColor = System.Drawing.Color.White
		Me.lbTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.lbTop.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbTop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lbTop.Location = New System.Drawing.Point(0, 0)
		Me.lbTop.Margin = New System.Windows.Forms.Padding(0)
		Me.lbTop.Name = "lbTop"
		Me.lbTop.Padding = New System.Windows.Forms.Padding(10)
		Me.lbTop.Size = New System.Drawing.Size(404, 48)
		Me.lbTop.TabIndex = 4
		Me.lbTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'llHelp
		'
		Me.llHelp.AutoSize = True
		Me.llHelp.BackColor = System.Drawing.Color.White
		Me.llHelp.Location = New System.Drawing.Point(340, 10)
		Me.llHelp.Name = "llHelp"
		Me.llHelp.Size = New System.Drawing.Size(33, 16)
		Me.llHelp.TabIndex = 6
		Me.llHelp.TabStop = True
		Me.llHelp.Text = "Help"
		Me.llHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.llHelp.Visible = False
		'
		'pnButtons
		'
		Me.pnButtons.AutoSize = False
		Me.pnButtons.BackColor = System.Drawing.Color.WhiteSmoke
		Me.pnButtons.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnButtons.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.Button1, Me.Button2, Me.Button3, Me.Button4})
		Me.pnButtons.Location = New System.Drawing.Point(0, 74)
		Me.pnButtons.Name = "pnButtons"
		Me.pnButtons.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
		Me.pnButtons.Size = New System.Drawing.Size(404, 48)
		Me.pnButtons.SizingGrip = False
		Me.pnButtons.TabIndex = 17
		'
		'ToolStripStatusLabel1
		'
		Me.ToolStripStatusLabel1.AutoSize = False
		Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0)
		Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
		Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(299, 48)
		Me.ToolStripStatusLabel1.Spring = True
		'
		'Button1
		'
		Me.Button1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.Button1.AutoSize = False
		Me.Button1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
		Me.Button1.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.Button1.Margin = New System.Windows.Forms.Padding(10, 12, 0, 12)
		Me.Button1.Name = "Button1"
		Me.Button1.Padding = New System.Windows.Forms.Padding(2)
		Me.Button1.ShowDropDownArrow = False
		Me.Button1.Size = New System.Drawing.Size(80, 24)
		Me.Button1.Text = "Button 1"
		'
		'Button2
		'
		Me.Button2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.Button2.AutoSize = False
		Me.Button2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
		Me.Button2.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.Button2.Margin = New System.Windows.Forms.Padding(10, 12, 0, 12)
		Me.Button2.Name = "Button2"
		Me.Button2.Padding = New System.Windows.Forms.Padding(2)
		Me.Button2.ShowDropDownArrow = False
		Me.Button2.Size = New System.Drawing.Size(80, 24)
		Me.Button2.Text = "Button 2"
		Me.Button2.Visible = False
		'
		'Button3
		'
		Me.Button3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.Button3.AutoSize = False
		Me.Button3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
		Me.Button3.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.Button3.Margin = New System.Windows.Forms.Padding(10, 12, 0, 12)
		Me.Button3.Name = "Button3"
		Me.Button3.Padding = New System.Windows.Forms.Padding(2)
		Me.Button3.ShowDropDownArrow = False
		Me.Button3.Size = New System.Drawing.Size(80, 24)
		Me.Button3.Text = "Button 3"
		Me.Button3.Visible = False
		'
		'Button4
		'
		Me.Button4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.Button4.AutoSize = False
		Me.Button4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
		Me.Button4.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.Button4.Margin = New System.Windows.Forms.Padding(10, 12, 0, 12)
		Me.Button4.Name = "Button4"
		Me.Button4.Padding = New System.Windows.Forms.Padding(2)
		Me.Button4.ShowDropDownArrow = False
		Me.Button4.Size = New System.Drawing.Size(80, 24)
		Me.Button4.Text = "Button 4"
		Me.Button4.Visible = False
		'
		'wbDetails
		'
		Me.wbDetails.AllowWebBrowserDrop = False
		Me.wbDetails.ContextMenuStrip = Me.cmContext
		Me.wbDetails.Dock = System.Windows.Forms.DockStyle.Top
		Me.wbDetails.IsWebBrowserContextMenuEnabled = False
		Me.wbDetails.Location = New System.Drawing.Point(0, 142)
		Me.wbDetails.Margin = New System.Windows.Forms.Padding(4)
		Me.wbDetails.MinimumSize = New System.Drawing.Size(20, 20)
		Me.wbDetails.Name = "wbDetails"
		Me.wbDetails.Size = New System.Drawing.Size(404, 120)
		Me.wbDetails.TabIndex = 0
		Me.wbDetails.Visible = False
		Me.wbDetails.WebBrowserShortcutsEnabled = False
		'
		'LblCaption
		'
		Me.LblCaption.AutoSize = True
		Me.LblCaption.BackColor = System.Drawing.Color.White
		Me.LblCaption.Location = New System.Drawing.Point(48, 16)
		Me.LblCaption.Name = "LblCaption"
		Me.LblCaption.Size = New System.Drawing.Size(49, 16)
		Me.LblCaption.TabIndex = 18
		Me.LblCaption.Text = "Caption"
		Me.LblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'chAction
		'
		Me.chAction.AutoSize = True
		Me.chAction.Dock = System.Windows.Forms.DockStyle.Top
		Me.chAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.chAction.Location = New System.Drawing.Point(0, 122)
		Me.chAction.Margin = New System.Windows.Forms.Padding(0)
		Me.chAction.Name = "chAction"
		Me.chAction.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
		Me.chAction.Size = New System.Drawing.Size(404, 20)
		Me.chAction.TabIndex = 19
		Me.chAction.Text = "Use this answer every time"
		Me.chAction.UseVisualStyleBackColor = True
		Me.chAction.Visible = False
		'
		'MessageDlg
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.AutoSize = True
		Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
		Me.BackColor = System.Drawing.Color.WhiteSmoke
		Me.ClientSize = New System.Drawing.Size(404, 302)
		Me.Controls.Add(Me.wbDetails)
		Me.Controls.Add(Me.chAction)
		Me.Controls.Add(Me.LblCaption)
		Me.Controls.Add(Me.llHelp)
		Me.Controls.Add(Me.pnButtons)
		Me.Controls.Add(Me.lbInfo)
		Me.Controls.Add(Me.lbTop)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(420, 0)
		Me.Name = "MessageDlg"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Message"
		Me.cmContext.ResumeLayout(False)
		Me.pnButtons.ResumeLayout(False)
		Me.pnButtons.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents wbDetails As WebBrowser
	Friend WithEvents cmContext As ContextMenuStrip
	Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
	Friend WithEvents lbInfo As Label
	Friend WithEvents lbTop As Label
	Friend WithEvents llHelp As LinkLabel
	Friend WithEvents pnButtons As StatusStrip
	Friend WithEvents Button1 As ToolStripDropDownButton
	Friend WithEvents Button2 As ToolStripDropDownButton
	Friend WithEvents Button3 As ToolStripDropDownButton
	Friend WithEvents Button4 As ToolStripDropDownButton
	Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
	Friend WithEvents LblCaption As Label
	Friend WithEvents chAction As CheckBox
End Class
