Partial Class ViewStrip
  Inherits ToolStripEx

  Friend WithEvents tResize As System.Windows.Forms.Timer

  Private components As System.ComponentModel.IContainer

  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.mnCollapse = New System.Windows.Forms.ToolStripButton()
    Me.tResize = New System.Windows.Forms.Timer(Me.components)
    Me.SuspendLayout
    '
    'mnCollapse
    '
    Me.mnCollapse.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.mnCollapse.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.mnCollapse.Image = Global.GarteFen.PackingPartnerV3.My.Resources.Resources.collapse
    Me.mnCollapse.ImageAlign = System.Drawing.ContentAlignment.TopCenter
    Me.mnCollapse.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
    Me.mnCollapse.Name = "mnCollapse"
    Me.mnCollapse.Padding = New System.Windows.Forms.Padding(2)
    Me.mnCollapse.Size = New System.Drawing.Size(143, 32)
    Me.mnCollapse.Text = "Collapse"
    Me.mnCollapse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    '
    'ViewStrip
    '
    Me.AutoSize = false
    Me.BackColor = System.Drawing.Color.WhiteSmoke
    Me.CanOverflow = false
    Me.Dock = System.Windows.Forms.DockStyle.Left
    Me.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ImageScalingSize = New System.Drawing.Size(24, 24)
    Me.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnCollapse})
    Me.Padding = New System.Windows.Forms.Padding(2)
    Me.Size = New System.Drawing.Size(150, 25)
    Me.Text = "Options"
    Me.ResumeLayout(false)

End Sub

  Friend WithEvents mnCollapse As ToolStripButton
End Class
