<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeckoAlertDlg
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
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.LblMsg = New System.Windows.Forms.Label()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.FlowPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.TxtResult = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.MainPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowPanel.SuspendLayout()
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnOK.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnOK.Location = New System.Drawing.Point(157, 11)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(67, 27)
        Me.BtnOK.TabIndex = 0
        Me.BtnOK.Text = "OK"
        '
        'LblMsg
        '
        Me.LblMsg.AutoSize = True
        Me.LblMsg.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblMsg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LblMsg.Location = New System.Drawing.Point(0, 0)
        Me.LblMsg.Margin = New System.Windows.Forms.Padding(0)
        Me.LblMsg.Name = "LblMsg"
        Me.LblMsg.Padding = New System.Windows.Forms.Padding(0, 0, 0, 8)
        Me.LblMsg.Size = New System.Drawing.Size(300, 23)
        Me.LblMsg.TabIndex = 1
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnCancel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BtnCancel.Location = New System.Drawing.Point(230, 11)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(67, 27)
        Me.BtnCancel.TabIndex = 1
        Me.BtnCancel.Text = "Cancel"
        '
        'FlowPanel
        '
        Me.FlowPanel.AutoSize = True
        Me.FlowPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowPanel.Controls.Add(Me.BtnCancel)
        Me.FlowPanel.Controls.Add(Me.BtnOK)
        Me.FlowPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowPanel.Location = New System.Drawing.Point(0, 45)
        Me.FlowPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowPanel.Name = "FlowPanel"
        Me.FlowPanel.Padding = New System.Windows.Forms.Padding(0, 8, 0, 0)
        Me.FlowPanel.Size = New System.Drawing.Size(300, 41)
        Me.FlowPanel.TabIndex = 2
        '
        'TxtResult
        '
        Me.TxtResult.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtResult.Dock = System.Windows.Forms.DockStyle.Top
        Me.TxtResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtResult.Location = New System.Drawing.Point(0, 23)
        Me.TxtResult.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtResult.Name = "TxtResult"
        Me.TxtResult.Size = New System.Drawing.Size(300, 22)
        Me.TxtResult.TabIndex = 3
        Me.TxtResult.Visible = False
        Me.TxtResult.WordWrap = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(127, 37)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(0, 0)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'MainPanel
        '
        Me.MainPanel.AutoSize = True
        Me.MainPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MainPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MainPanel.ColumnCount = 1
        Me.MainPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.MainPanel.Controls.Add(Me.FlowPanel, 0, 2)
        Me.MainPanel.Controls.Add(Me.LblMsg, 0, 0)
        Me.MainPanel.Controls.Add(Me.TxtResult, 0, 1)
        Me.MainPanel.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.MainPanel.Location = New System.Drawing.Point(8, 8)
        Me.MainPanel.MaximumSize = New System.Drawing.Size(600, 0)
        Me.MainPanel.MinimumSize = New System.Drawing.Size(300, 0)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.RowCount = 3
        Me.MainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.MainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainPanel.Size = New System.Drawing.Size(300, 86)
        Me.MainPanel.TabIndex = 5
        '
        'GeckoAlertDlg
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(317, 108)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(320, 35)
        Me.Name = "GeckoAlertDlg"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Message"
        Me.FlowPanel.ResumeLayout(False)
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnOK As Button
    Friend WithEvents LblMsg As Label
    Friend WithEvents BtnCancel As Button
    Friend WithEvents FlowPanel As FlowLayoutPanel
    Friend WithEvents TxtResult As TextBox
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents MainPanel As TableLayoutPanel
End Class
