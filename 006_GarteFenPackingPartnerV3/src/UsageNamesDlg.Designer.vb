<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UsageNamesDlg
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UsageNamesDlg))
        Me.pnAccount = New GarteFen.Extensions.PanelEx()
        Me.LstNames = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblAccount = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.sStrip = New StatusStripEx()
        Me.LblDesc = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.pnAccount.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnAccount
        '
        Me.pnAccount.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.pnAccount.AutoSize = True
        Me.pnAccount.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnAccount.AutoValidate = System.Windows.Forms.AutoValidate.Disable
        Me.pnAccount.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnAccount.Caption = ""
        Me.pnAccount.CaptionLeft = True
        Me.pnAccount.CausesValidation = False
        Me.pnAccount.Controls.Add(Me.LstNames)
        Me.pnAccount.Controls.Add(Me.Label1)
        Me.pnAccount.Controls.Add(Me.LblAccount)
        Me.pnAccount.Controls.Add(Me.Label2)
        Me.pnAccount.Divider = False
        Me.pnAccount.Divider3D = False
        Me.pnAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnAccount.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnAccount.HelpText = "Help"
        Me.pnAccount.Image = Nothing
        Me.pnAccount.Location = New System.Drawing.Point(0, 0)
        Me.pnAccount.Margin = New System.Windows.Forms.Padding(5, 10, 5, 5)
        Me.pnAccount.Name = "pnAccount"
        Me.pnAccount.Padding = New System.Windows.Forms.Padding(9, 5, 9, 0)
        Me.pnAccount.ShowHelp = False
        Me.pnAccount.Size = New System.Drawing.Size(384, 201)
        Me.pnAccount.TabIndex = 7
        '
        'LstNames
        '
        Me.LstNames.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstNames.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstNames.FormattingEnabled = True
        Me.LstNames.ItemHeight = 16
        Me.LstNames.Location = New System.Drawing.Point(9, 93)
        Me.LstNames.Name = "LstNames"
        Me.LstNames.Size = New System.Drawing.Size(366, 108)
        Me.LstNames.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 75)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.Label1.Size = New System.Drawing.Size(111, 18)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Account to replace:"
        '
        'LblAccount
        '
        Me.LblAccount.AutoSize = True
        Me.LblAccount.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblAccount.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAccount.Location = New System.Drawing.Point(9, 49)
        Me.LblAccount.Margin = New System.Windows.Forms.Padding(0)
        Me.LblAccount.Name = "LblAccount"
        Me.LblAccount.Padding = New System.Windows.Forms.Padding(0, 0, 0, 10)
        Me.LblAccount.Size = New System.Drawing.Size(107, 26)
        Me.LblAccount.TabIndex = 20
        Me.LblAccount.Text = "eBay - sampleseller"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(9, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(366, 44)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "You are using the maximum number of accounts. To collect from this account, pleas" & _
    "e replace an existing one."
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblDesc, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 201)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(384, 40)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 19
        '
        'LblDesc
        '
        Me.LblDesc.Margin = New System.Windows.Forms.Padding(5, 3, 0, 2)
        Me.LblDesc.Name = "LblDesc"
        Me.LblDesc.Size = New System.Drawing.Size(246, 35)
        Me.LblDesc.Spring = True
        Me.LblDesc.Text = "Bronze subscription, collect from 2 accounts"
        Me.LblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnSave
        '
        Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSave.Enabled = False
        Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
        Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnSave.ShowDropDownArrow = False
        Me.BtnSave.Size = New System.Drawing.Size(57, 24)
        Me.BtnSave.Text = "Replace"
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(51, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'UsageNamesDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(384, 241)
        Me.Controls.Add(Me.pnAccount)
        Me.Controls.Add(Me.sStrip)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "UsageNamesDlg"
        Me.Text = "Replace Account"
        Me.pnAccount.ResumeLayout(False)
        Me.pnAccount.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnAccount As GarteFen.Extensions.PanelEx
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents LblDesc As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents LstNames As System.Windows.Forms.ListBox
    Friend WithEvents LblAccount As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
