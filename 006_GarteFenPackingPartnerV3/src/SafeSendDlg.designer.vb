<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SafeSendDlg
    Inherits HelpForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SafeSendDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LblImport = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSend = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnClose = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TxtBody = New System.Windows.Forms.TextBox()
        Me.LstCreds = New System.Windows.Forms.CheckedListBox()
        Me.LstPasswords = New System.Windows.Forms.CheckedListBox()
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LstFiles = New System.Windows.Forms.CheckedListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.BtnFiles = New System.Windows.Forms.Button()
        Me.TxtSender = New System.Windows.Forms.TextBox()
        Me.LstLogs = New System.Windows.Forms.CheckedListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.sStrip.SuspendLayout()
        Me.OptionLayout1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.LblImport, Me.BtnSend, Me.BtnClose})
        Me.sStrip.Location = New System.Drawing.Point(10, 413)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(764, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 4
        '
        'lbCaption
        '
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(625, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblImport
        '
        Me.LblImport.Name = "LblImport"
        Me.LblImport.Size = New System.Drawing.Size(0, 43)
        '
        'BtnSend
        '
        Me.BtnSend.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnSend.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnSend.Image = CType(resources.GetObject("BtnSend.Image"), System.Drawing.Image)
        Me.BtnSend.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnSend.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnSend.Name = "BtnSend"
        Me.BtnSend.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnSend.ShowDropDownArrow = False
        Me.BtnSend.Size = New System.Drawing.Size(57, 28)
        Me.BtnSend.Text = "Send"
        '
        'BtnClose
        '
        Me.BtnClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnClose.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnClose.ShowDropDownArrow = False
        Me.BtnClose.Size = New System.Drawing.Size(59, 28)
        Me.BtnClose.Text = "Close"
        '
        'TxtBody
        '
        Me.TxtBody.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtBody.Location = New System.Drawing.Point(396, 42)
        Me.TxtBody.Margin = New System.Windows.Forms.Padding(4)
        Me.TxtBody.Multiline = True
        Me.TxtBody.Name = "TxtBody"
        Me.TxtBody.Size = New System.Drawing.Size(364, 40)
        Me.TxtBody.TabIndex = 5
        '
        'LstCreds
        '
        Me.LstCreds.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstCreds.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstCreds.FormattingEnabled = True
        Me.LstCreds.IntegralHeight = False
        Me.LstCreds.Location = New System.Drawing.Point(3, 273)
        Me.LstCreds.Name = "LstCreds"
        Me.LstCreds.Size = New System.Drawing.Size(366, 102)
        Me.LstCreds.TabIndex = 11
        '
        'LstPasswords
        '
        Me.LstPasswords.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstPasswords.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstPasswords.FormattingEnabled = True
        Me.LstPasswords.IntegralHeight = False
        Me.LstPasswords.Location = New System.Drawing.Point(3, 127)
        Me.LstPasswords.Name = "LstPasswords"
        Me.LstPasswords.Size = New System.Drawing.Size(366, 102)
        Me.LstPasswords.TabIndex = 10
        '
        'OptionLayout1
        '
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.ColumnCount = 3
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptionLayout1.Controls.Add(Me.LstLogs, 2, 3)
        Me.OptionLayout1.Controls.Add(Me.Label6, 2, 2)
        Me.OptionLayout1.Controls.Add(Me.Label5, 0, 0)
        Me.OptionLayout1.Controls.Add(Me.LstFiles, 2, 6)
        Me.OptionLayout1.Controls.Add(Me.Label4, 2, 5)
        Me.OptionLayout1.Controls.Add(Me.LstCreds, 0, 6)
        Me.OptionLayout1.Controls.Add(Me.Label1, 2, 0)
        Me.OptionLayout1.Controls.Add(Me.TxtBody, 2, 1)
        Me.OptionLayout1.Controls.Add(Me.Label3, 0, 5)
        Me.OptionLayout1.Controls.Add(Me.Label2, 0, 2)
        Me.OptionLayout1.Controls.Add(Me.LstPasswords, 0, 3)
        Me.OptionLayout1.Controls.Add(Me.BtnFiles, 2, 7)
        Me.OptionLayout1.Controls.Add(Me.TxtSender, 0, 1)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionLayout1.Location = New System.Drawing.Point(10, 0)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.RowCount = 7
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.OptionLayout1.Size = New System.Drawing.Size(764, 413)
        Me.OptionLayout1.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 10, 5, 5)
        Me.Label5.Size = New System.Drawing.Size(54, 32)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Sender"
        '
        'LstFiles
        '
        Me.LstFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstFiles.FormattingEnabled = True
        Me.LstFiles.IntegralHeight = False
        Me.LstFiles.Location = New System.Drawing.Point(395, 273)
        Me.LstFiles.Name = "LstFiles"
        Me.LstFiles.Size = New System.Drawing.Size(366, 102)
        Me.LstFiles.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(395, 235)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 10, 5, 5)
        Me.Label4.Size = New System.Drawing.Size(38, 32)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Files"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(395, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 10, 5, 5)
        Me.Label1.Size = New System.Drawing.Size(48, 32)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Notes"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Location = New System.Drawing.Point(3, 235)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(0, 10, 5, 5)
        Me.Label3.Size = New System.Drawing.Size(78, 32)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Credentials"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(3, 89)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 10, 5, 5)
        Me.Label2.Size = New System.Drawing.Size(75, 32)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Passwords"
        '
        'BtnFiles
        '
        Me.BtnFiles.AutoSize = True
        Me.BtnFiles.Dock = System.Windows.Forms.DockStyle.Top
        Me.BtnFiles.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.BtnFiles.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnFiles.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.BtnFiles.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.BtnFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnFiles.Location = New System.Drawing.Point(395, 381)
        Me.BtnFiles.Margin = New System.Windows.Forms.Padding(3, 3, 3, 2)
        Me.BtnFiles.Name = "BtnFiles"
        Me.BtnFiles.Size = New System.Drawing.Size(366, 29)
        Me.BtnFiles.TabIndex = 14
        Me.BtnFiles.Text = "Select files"
        Me.BtnFiles.UseVisualStyleBackColor = True
        '
        'TxtSender
        '
        Me.TxtSender.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtSender.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtSender.Location = New System.Drawing.Point(5, 46)
        Me.TxtSender.Margin = New System.Windows.Forms.Padding(5, 8, 4, 5)
        Me.TxtSender.Name = "TxtSender"
        Me.TxtSender.Size = New System.Drawing.Size(363, 18)
        Me.TxtSender.TabIndex = 16
        '
        'LstLogs
        '
        Me.LstLogs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LstLogs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstLogs.FormattingEnabled = True
        Me.LstLogs.IntegralHeight = False
        Me.LstLogs.Location = New System.Drawing.Point(395, 127)
        Me.LstLogs.Name = "LstLogs"
        Me.LstLogs.Size = New System.Drawing.Size(366, 102)
        Me.LstLogs.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label6.Location = New System.Drawing.Point(395, 89)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(0, 10, 5, 5)
        Me.Label6.Size = New System.Drawing.Size(41, 32)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Logs"
        '
        'SafeSendDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.OptionLayout1)
        Me.Controls.Add(Me.sStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "SafeSendDlg"
        Me.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send Secure Information"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.OptionLayout1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblImport As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSend As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnClose As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TxtBody As System.Windows.Forms.TextBox
    Friend WithEvents LstCreds As System.Windows.Forms.CheckedListBox
    Friend WithEvents LstPasswords As System.Windows.Forms.CheckedListBox
    Friend WithEvents sStrip As GarteFen.PackingPartnerV3.StatusStripEx
    Friend WithEvents OptionLayout1 As GarteFen.PackingPartnerV3.OptionLayout
    Friend WithEvents LstFiles As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BtnFiles As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TxtSender As System.Windows.Forms.TextBox
    Friend WithEvents LstLogs As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
