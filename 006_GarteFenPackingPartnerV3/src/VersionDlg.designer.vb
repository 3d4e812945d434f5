<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VersionDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VersionDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnAccept = New System.Windows.Forms.ToolStripDropDownButton()
        Me.chIssue = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblDOMView = New System.Windows.Forms.Label()
        Me.LblWebView = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.AutoSize = False
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.BtnAccept})
        Me.sStrip.Location = New System.Drawing.Point(0, 104)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(384, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 18
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(279, 48)
        Me.ToolStripStatusLabel1.Spring = True
        '
        'BtnAccept
        '
        Me.BtnAccept.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAccept.AutoSize = False
        Me.BtnAccept.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnAccept.Image = CType(resources.GetObject("BtnAccept.Image"), System.Drawing.Image)
        Me.BtnAccept.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAccept.Margin = New System.Windows.Forms.Padding(10, 12, 0, 12)
        Me.BtnAccept.Name = "BtnAccept"
        Me.BtnAccept.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnAccept.ShowDropDownArrow = False
        Me.BtnAccept.Size = New System.Drawing.Size(80, 24)
        Me.BtnAccept.Text = "Close"
        '
        'chIssue
        '
        Me.chIssue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chIssue.AutoSize = True
        Me.chIssue.Location = New System.Drawing.Point(13, 129)
        Me.chIssue.Name = "chIssue"
        Me.chIssue.Size = New System.Drawing.Size(15, 14)
        Me.chIssue.TabIndex = 20
        Me.chIssue.UseVisualStyleBackColor = True
        Me.chIssue.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(5)
        Me.Label1.Size = New System.Drawing.Size(121, 26)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "DOMView2 version "
        '
        'LblDOMView
        '
        Me.LblDOMView.AutoSize = True
        Me.LblDOMView.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblDOMView.Location = New System.Drawing.Point(0, 26)
        Me.LblDOMView.Name = "LblDOMView"
        Me.LblDOMView.Padding = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.LblDOMView.Size = New System.Drawing.Size(73, 26)
        Me.LblDOMView.TabIndex = 22
        Me.LblDOMView.Text = "DomView"
        '
        'LblWebView
        '
        Me.LblWebView.AutoSize = True
        Me.LblWebView.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblWebView.Location = New System.Drawing.Point(0, 78)
        Me.LblWebView.Name = "LblWebView"
        Me.LblWebView.Padding = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.LblWebView.Size = New System.Drawing.Size(72, 26)
        Me.LblWebView.TabIndex = 24
        Me.LblWebView.Text = "WebView"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Location = New System.Drawing.Point(0, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(5)
        Me.Label4.Size = New System.Drawing.Size(117, 26)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "WebView2 version "
        '
        'VersionDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(384, 161)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.LblWebView)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LblDOMView)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chIssue)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MinimumSize = New System.Drawing.Size(400, 0)
        Me.Name = "VersionDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Browser version"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents BtnAccept As ToolStripDropDownButton
    Friend WithEvents chIssue As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LblDOMView As Label
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents LblWebView As Label
    Friend WithEvents Label4 As Label
End Class
