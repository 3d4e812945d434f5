<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportSalesDlg
    Inherits HForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportSalesDlg))
        Me.btCancel = New System.Windows.Forms.Button()
        Me.lbFailed = New System.Windows.Forms.Label()
        Me.lbRemain = New System.Windows.Forms.Label()
        Me.lbProgress = New System.Windows.Forms.Label()
        Me.pBar = New GarteFen.Extensions.SHProgress()
        Me.pbConnect = New System.Windows.Forms.PictureBox()
        CType(Me.pbConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btCancel
        '
        Me.btCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btCancel.Location = New System.Drawing.Point(312, 70)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(3, 10, 3, 3)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(70, 24)
        Me.btCancel.TabIndex = 10
        Me.btCancel.Text = "Cancel"
        '
        'lbFailed
        '
        Me.lbFailed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbFailed.BackColor = System.Drawing.Color.Transparent
        Me.lbFailed.Location = New System.Drawing.Point(316, 29)
        Me.lbFailed.Name = "lbFailed"
        Me.lbFailed.Size = New System.Drawing.Size(66, 17)
        Me.lbFailed.TabIndex = 24
        Me.lbFailed.Text = "Failed: 0"
        Me.lbFailed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbRemain
        '
        Me.lbRemain.AutoSize = True
        Me.lbRemain.BackColor = System.Drawing.Color.Transparent
        Me.lbRemain.Location = New System.Drawing.Point(50, 31)
        Me.lbRemain.Name = "lbRemain"
        Me.lbRemain.Size = New System.Drawing.Size(86, 13)
        Me.lbRemain.TabIndex = 22
        Me.lbRemain.Text = "Estimating time..."
        Me.lbRemain.UseMnemonic = False
        '
        'lbProgress
        '
        Me.lbProgress.BackColor = System.Drawing.Color.Transparent
        Me.lbProgress.Location = New System.Drawing.Point(50, 9)
        Me.lbProgress.Name = "lbProgress"
        Me.lbProgress.Size = New System.Drawing.Size(285, 13)
        Me.lbProgress.TabIndex = 20
        Me.lbProgress.Text = "Contacting Site..."
        Me.lbProgress.UseMnemonic = False
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(12, 59)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(370, 8)
        Me.pBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pBar.TabIndex = 19
        '
        'pbConnect
        '
        Me.pbConnect.BackColor = System.Drawing.Color.Transparent
        Me.pbConnect.Image = CType(resources.GetObject("pbConnect.Image"), System.Drawing.Image)
        Me.pbConnect.Location = New System.Drawing.Point(12, 12)
        Me.pbConnect.Name = "pbConnect"
        Me.pbConnect.Size = New System.Drawing.Size(32, 32)
        Me.pbConnect.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbConnect.TabIndex = 21
        Me.pbConnect.TabStop = False
        Me.pbConnect.Tag = "1"
        '
        'ImportSalesDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 106)
        Me.Controls.Add(Me.lbFailed)
        Me.Controls.Add(Me.lbRemain)
        Me.Controls.Add(Me.lbProgress)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.pbConnect)
        Me.Controls.Add(Me.btCancel)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportSalesDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Sales Records"
        CType(Me.pbConnect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btCancel As Button
    Friend WithEvents lbFailed As Label
    Friend WithEvents lbRemain As Label
    Friend WithEvents lbProgress As Label
    Friend WithEvents pbConnect As PictureBox
    Friend WithEvents pBar As GarteFen.Extensions.SHProgress
End Class
