<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend NotInheritable Class MsgBoxEx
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MsgBoxEx))
        Me.lbCaption = New System.Windows.Forms.Label()
        Me.pnButtons = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.pnDetails = New System.Windows.Forms.Panel()
        Me.btDetails = New System.Windows.Forms.Button()
        Me.chAction = New System.Windows.Forms.CheckBox()
        Me.wbDetails = New System.Windows.Forms.WebBrowser()
        Me.cmContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lbInfo = New System.Windows.Forms.Label()
        Me.lbTop = New System.Windows.Forms.Label()
        Me.lbDetails = New System.Windows.Forms.Label()
        Me.llHelp = New System.Windows.Forms.LinkLabel()
        Me.pnButtons.SuspendLayout()
        Me.pnDetails.SuspendLayout()
        Me.cmContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbCaption
        '
        Me.lbCaption.AutoSize = True
        Me.lbCaption.BackColor = System.Drawing.Color.White
        Me.lbCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbCaption.Location = New System.Drawing.Point(43, 10)
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(0, 15)
        Me.lbCaption.TabIndex = 1
        Me.lbCaption.UseMnemonic = False
        '
        'pnButtons
        '
        Me.pnButtons.AutoSize = True
        Me.pnButtons.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnButtons.Controls.Add(Me.Button1)
        Me.pnButtons.Controls.Add(Me.Button2)
        Me.pnButtons.Controls.Add(Me.Button3)
        Me.pnButtons.Controls.Add(Me.Button4)
        Me.pnButtons.Location = New System.Drawing.Point(3, 44)
        Me.pnButtons.Name = "pnButtons"
        Me.pnButtons.Size = New System.Drawing.Size(367, 38)
        Me.pnButtons.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Location = New System.Drawing.Point(6, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Location = New System.Drawing.Point(97, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(85, 25)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "2"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'Button3
        '
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Location = New System.Drawing.Point(188, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(85, 25)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "3"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button4
        '
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Location = New System.Drawing.Point(279, 10)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(85, 25)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "4"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'pnDetails
        '
        Me.pnDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnDetails.Controls.Add(Me.btDetails)
        Me.pnDetails.Controls.Add(Me.chAction)
        Me.pnDetails.Location = New System.Drawing.Point(0, 85)
        Me.pnDetails.Name = "pnDetails"
        Me.pnDetails.Size = New System.Drawing.Size(382, 34)
        Me.pnDetails.TabIndex = 3
        Me.pnDetails.Visible = False
        '
        'btDetails
        '
        Me.btDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDetails.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.btDetails.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btDetails.Location = New System.Drawing.Point(294, 5)
        Me.btDetails.Name = "btDetails"
        Me.btDetails.Size = New System.Drawing.Size(85, 25)
        Me.btDetails.TabIndex = 0
        Me.btDetails.Text = "Details >>"
        Me.btDetails.UseVisualStyleBackColor = True
        Me.btDetails.Visible = False
        '
        'chAction
        '
        Me.chAction.AutoSize = True
        Me.chAction.Dock = System.Windows.Forms.DockStyle.Left
        Me.chAction.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chAction.Location = New System.Drawing.Point(0, 0)
        Me.chAction.Margin = New System.Windows.Forms.Padding(0)
        Me.chAction.Name = "chAction"
        Me.chAction.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.chAction.Size = New System.Drawing.Size(163, 34)
        Me.chAction.TabIndex = 0
        Me.chAction.Text = "Use this answer every time"
        Me.chAction.UseVisualStyleBackColor = True
        Me.chAction.Visible = False
        '
        'wbDetails
        '
        Me.wbDetails.AllowWebBrowserDrop = False
        Me.wbDetails.ContextMenuStrip = Me.cmContext
        Me.wbDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.wbDetails.IsWebBrowserContextMenuEnabled = False
        Me.wbDetails.Location = New System.Drawing.Point(0, 124)
        Me.wbDetails.Margin = New System.Windows.Forms.Padding(4)
        Me.wbDetails.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbDetails.Name = "wbDetails"
        Me.wbDetails.Size = New System.Drawing.Size(384, 124)
        Me.wbDetails.TabIndex = 0
        Me.wbDetails.Visible = False
        Me.wbDetails.WebBrowserShortcutsEnabled = False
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
        Me.lbInfo.Location = New System.Drawing.Point(43, 42)
        Me.lbInfo.Name = "lbInfo"
        Me.lbInfo.Size = New System.Drawing.Size(0, 15)
        Me.lbInfo.TabIndex = 2
        Me.lbInfo.UseMnemonic = False
        '
        'lbTop
        '
        Me.lbTop.BackColor = System.Drawing.Color.White
        Me.lbTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbTop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbTop.Location = New System.Drawing.Point(0, 0)
        Me.lbTop.Name = "lbTop"
        Me.lbTop.Size = New System.Drawing.Size(384, 36)
        Me.lbTop.TabIndex = 4
        '
        'lbDetails
        '
        Me.lbDetails.Location = New System.Drawing.Point(5, 172)
        Me.lbDetails.Name = "lbDetails"
        Me.lbDetails.Size = New System.Drawing.Size(14, 124)
        Me.lbDetails.TabIndex = 5
        Me.lbDetails.Visible = False
        '
        'llHelp
        '
        Me.llHelp.AutoSize = True
        Me.llHelp.BackColor = System.Drawing.Color.White
        Me.llHelp.Location = New System.Drawing.Point(340, 10)
        Me.llHelp.Name = "llHelp"
        Me.llHelp.Size = New System.Drawing.Size(30, 15)
        Me.llHelp.TabIndex = 6
        Me.llHelp.TabStop = True
        Me.llHelp.Text = "Help"
        Me.llHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.llHelp.Visible = False
        '
        'MsgBoxEx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(384, 248)
        Me.Controls.Add(Me.llHelp)
        Me.Controls.Add(Me.lbInfo)
        Me.Controls.Add(Me.wbDetails)
        Me.Controls.Add(Me.pnDetails)
        Me.Controls.Add(Me.pnButtons)
        Me.Controls.Add(Me.lbCaption)
        Me.Controls.Add(Me.lbTop)
        Me.Controls.Add(Me.lbDetails)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(360, 35)
        Me.Name = "MsgBoxEx"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Message"
        Me.pnButtons.ResumeLayout(False)
        Me.pnDetails.ResumeLayout(False)
        Me.pnDetails.PerformLayout()
        Me.cmContext.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbCaption As Label
    Friend WithEvents pnButtons As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents pnDetails As Panel
    Friend WithEvents btDetails As Button
    Friend WithEvents chAction As CheckBox
    Friend WithEvents wbDetails As WebBrowser
    Friend WithEvents cmContext As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lbInfo As Label
    Friend WithEvents lbTop As Label
    Friend WithEvents lbDetails As Label
    Friend WithEvents llHelp As LinkLabel
End Class
