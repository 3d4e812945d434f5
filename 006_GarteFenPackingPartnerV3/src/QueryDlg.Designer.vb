<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryDlg))
        Me.sStrip = New StatusStripEx
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.BtnIgnore = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnAccept = New System.Windows.Forms.ToolStripDropDownButton
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton
        Me.fpControls = New TableLayout
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnIgnore, Me.BtnAccept, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(7, 115)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(430, 40)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 19
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(247, 35)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'BtnIgnore
        '
        Me.BtnIgnore.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnIgnore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnIgnore.Image = CType(resources.GetObject("BtnIgnore.Image"), System.Drawing.Image)
        Me.BtnIgnore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnIgnore.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnIgnore.Name = "BtnIgnore"
        Me.BtnIgnore.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnIgnore.ShowDropDownArrow = False
        Me.BtnIgnore.Size = New System.Drawing.Size(50, 24)
        Me.BtnIgnore.Text = "Ignore"
        '
        'BtnAccept
        '
        Me.BtnAccept.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnAccept.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnAccept.Image = CType(resources.GetObject("BtnAccept.Image"), System.Drawing.Image)
        Me.BtnAccept.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnAccept.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnAccept.Name = "BtnAccept"
        Me.BtnAccept.Padding = New System.Windows.Forms.Padding(2)
        Me.BtnAccept.ShowDropDownArrow = False
        Me.BtnAccept.Size = New System.Drawing.Size(53, 24)
        Me.BtnAccept.Text = "Accept"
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
        'fpControls
        '
        Me.fpControls.AutoSize = True
        Me.fpControls.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.fpControls.ColumnCount = 1
        Me.fpControls.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.fpControls.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.fpControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpControls.Location = New System.Drawing.Point(7, 6)
        Me.fpControls.Name = "fpControls"
        Me.fpControls.Size = New System.Drawing.Size(430, 0)
        Me.fpControls.TabIndex = 1
        '
        'QueryDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(444, 161)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.fpControls)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "QueryDlg"
        Me.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fpControls As TableLayout
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnIgnore As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnAccept As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
End Class
