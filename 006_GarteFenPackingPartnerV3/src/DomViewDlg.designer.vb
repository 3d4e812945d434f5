<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DomViewDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DomViewDlg))
        Me.tStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.BtnReload = New System.Windows.Forms.ToolStripButton()
        Me.BtnBreak = New System.Windows.Forms.ToolStripButton()
        Me.BtnNext = New System.Windows.Forms.ToolStripButton()
        Me.tStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tStrip
        '
        Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BtnReload, Me.BtnBreak, Me.BtnNext})
        Me.tStrip.Location = New System.Drawing.Point(0, 0)
        Me.tStrip.Name = "tStrip"
        Me.tStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.tStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tStrip.Size = New System.Drawing.Size(884, 51)
        Me.tStrip.TabIndex = 3
        Me.tStrip.Text = "ToolStrip1"
        '
        'BtnReload
        '
        Me.BtnReload.Image = CType(resources.GetObject("BtnReload.Image"), System.Drawing.Image)
        Me.BtnReload.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnReload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnReload.Name = "BtnReload"
        Me.BtnReload.Size = New System.Drawing.Size(48, 44)
        Me.BtnReload.Text = "Reload"
        Me.BtnReload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnReload.ToolTipText = "Reload browser"
        '
        'BtnBreak
        '
        Me.BtnBreak.Checked = True
        Me.BtnBreak.CheckOnClick = True
        Me.BtnBreak.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BtnBreak.Image = CType(resources.GetObject("BtnBreak.Image"), System.Drawing.Image)
        Me.BtnBreak.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnBreak.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnBreak.Name = "BtnBreak"
        Me.BtnBreak.Size = New System.Drawing.Size(41, 44)
        Me.BtnBreak.Text = "Break"
        Me.BtnBreak.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnBreak.ToolTipText = "Continue"
        '
        'BtnNext
        '
        Me.BtnNext.Image = CType(resources.GetObject("BtnNext.Image"), System.Drawing.Image)
        Me.BtnNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(60, 44)
        Me.BtnNext.Text = "Continue"
        Me.BtnNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnNext.ToolTipText = "Continue"
        '
        'DomViewDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.tStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DomViewDlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Browser Viewer"
        Me.tStrip.ResumeLayout(False)
        Me.tStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tStrip As ToolStripEx
    Friend WithEvents BtnNext As ToolStripButton
    Friend WithEvents BtnReload As ToolStripButton
    Friend WithEvents BtnBreak As ToolStripButton
End Class
