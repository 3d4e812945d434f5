<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProgressDlg))
        Me.lbProgress = New System.Windows.Forms.Label()
        Me.pbProgress = New GarteFen.Extensions.SHProgress()
        Me.sStrip = New StatusStripEx()
        Me.LblMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbProgress
        '
        Me.lbProgress.AutoSize = True
        Me.lbProgress.Location = New System.Drawing.Point(12, 9)
        Me.lbProgress.Name = "lbProgress"
        Me.lbProgress.Size = New System.Drawing.Size(53, 16)
        Me.lbProgress.TabIndex = 16
        Me.lbProgress.Text = "Progress"
        Me.lbProgress.UseMnemonic = False
        '
        'pbProgress
        '
        Me.pbProgress.Location = New System.Drawing.Point(12, 37)
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(360, 11)
        Me.pbProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbProgress.TabIndex = 14
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblMessage, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 57)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(384, 34)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 35
        '
        'LblMessage
        '
        Me.LblMessage.Margin = New System.Windows.Forms.Padding(10)
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(286, 14)
        Me.LblMessage.Spring = True
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnCancel
        '
        Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
        Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(5)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnCancel.ShowDropDownArrow = False
        Me.BtnCancel.Size = New System.Drawing.Size(51, 24)
        Me.BtnCancel.Text = "Cancel"
        '
        'ProgressDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 91)
        Me.ControlBox = False
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.lbProgress)
        Me.Controls.Add(Me.pbProgress)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProgressDlg"
        Me.Opacity = 0.8R
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Progress"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbProgress As System.Windows.Forms.Label
    Friend WithEvents pbProgress As GarteFen.Extensions.SHProgress
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents LblMessage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
End Class
