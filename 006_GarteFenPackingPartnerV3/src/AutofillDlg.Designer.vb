<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutofillDlg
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutofillDlg))
    Me.sStrip = New StatusStripEx()
    Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
    Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
    Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
    Me.tStrip = New ToolStripEx()
    Me.TxtFilter = New TSInputBox(Me.components)
    Me.BtnReveal = New System.Windows.Forms.ToolStripButton()
    Me.BtnDelete = New System.Windows.Forms.ToolStripButton()
    Me.TblView = New HTMLTable()
    Me.sStrip.SuspendLayout()
    Me.tStrip.SuspendLayout()
    Me.SuspendLayout()
    '
    'sStrip
    '
    Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
    Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
    Me.sStrip.Location = New System.Drawing.Point(0, 473)
    Me.sStrip.Name = "sStrip"
    Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
    Me.sStrip.Size = New System.Drawing.Size(784, 48)
    Me.sStrip.SizingGrip = False
    Me.sStrip.TabIndex = 16
    '
    'ToolStripStatusLabel2
    '
    Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
    Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(638, 43)
    Me.ToolStripStatusLabel2.Spring = True
    '
    'BtnSave
    '
    Me.BtnSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.BtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.BtnSave.Image = CType(resources.GetObject("BtnSave.Image"), System.Drawing.Image)
    Me.BtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.BtnSave.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
    Me.BtnSave.Name = "BtnSave"
    Me.BtnSave.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
    Me.BtnSave.ShowDropDownArrow = False
    Me.BtnSave.Size = New System.Drawing.Size(56, 28)
    Me.BtnSave.Text = "Save"
    '
    'BtnCancel
    '
    Me.BtnCancel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.BtnCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
    Me.BtnCancel.Image = CType(resources.GetObject("BtnCancel.Image"), System.Drawing.Image)
    Me.BtnCancel.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.BtnCancel.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
    Me.BtnCancel.Name = "BtnCancel"
    Me.BtnCancel.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
    Me.BtnCancel.ShowDropDownArrow = False
    Me.BtnCancel.Size = New System.Drawing.Size(67, 28)
    Me.BtnCancel.Text = "Cancel"
    '
    'tStrip
    '
    Me.tStrip.BackColor = System.Drawing.Color.WhiteSmoke
    Me.tStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.tStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.tStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtFilter, Me.BtnReveal, Me.BtnDelete})
    Me.tStrip.Location = New System.Drawing.Point(0, 0)
    Me.tStrip.Name = "tStrip"
    Me.tStrip.Padding = New System.Windows.Forms.Padding(5, 2, 12, 2)
    Me.tStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
    Me.tStrip.Size = New System.Drawing.Size(784, 37)
    Me.tStrip.TabIndex = 18
    Me.tStrip.Text = "ToolStrip1"
    '
    'TxtFilter
    '
    Me.TxtFilter.AcceptsReturn = True
    Me.TxtFilter.AcceptsTab = True
    Me.TxtFilter.AutoSize = False
    Me.TxtFilter.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TxtFilter.ClearVisible = True
    Me.TxtFilter.Delay = 700
    Me.TxtFilter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
    Me.TxtFilter.Margin = New System.Windows.Forms.Padding(0)
    Me.TxtFilter.MinWidth = 150
    Me.TxtFilter.Name = "TxtFilter"
    Me.TxtFilter.Padding = New System.Windows.Forms.Padding(4)
    Me.TxtFilter.Prompt = "Filter entries"
    Me.TxtFilter.SelectOnFocus = True
    Me.TxtFilter.Size = New System.Drawing.Size(150, 26)
    '
    'BtnReveal
    '
    Me.BtnReveal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.BtnReveal.AutoSize = False
    Me.BtnReveal.CheckOnClick = True
    Me.BtnReveal.Image = CType(resources.GetObject("BtnReveal.Image"), System.Drawing.Image)
    Me.BtnReveal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.BtnReveal.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.BtnReveal.Name = "BtnReveal"
    Me.BtnReveal.Padding = New System.Windows.Forms.Padding(1)
    Me.BtnReveal.Size = New System.Drawing.Size(125, 30)
    Me.BtnReveal.Text = "Show Passwords"
    Me.BtnReveal.ToolTipText = "Show passwords"
    '
    'BtnDelete
    '
    Me.BtnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.BtnDelete.AutoSize = False
    Me.BtnDelete.Image = CType(resources.GetObject("BtnDelete.Image"), System.Drawing.Image)
    Me.BtnDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
    Me.BtnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.BtnDelete.Name = "BtnDelete"
    Me.BtnDelete.Padding = New System.Windows.Forms.Padding(1)
    Me.BtnDelete.Size = New System.Drawing.Size(125, 30)
    Me.BtnDelete.Text = "Delete selected"
    Me.BtnDelete.ToolTipText = "Delete selected passwords"
    '
    'TblView
    '
    Me.TblView.BackColor = System.Drawing.Color.WhiteSmoke
    Me.TblView.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TblView.Location = New System.Drawing.Point(0, 37)
    Me.TblView.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.TblView.Name = "TblView"
    Me.TblView.Size = New System.Drawing.Size(784, 436)
    Me.TblView.TabIndex = 17
    '
    'AutofillDlg
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.WhiteSmoke
    Me.ClientSize = New System.Drawing.Size(784, 521)
    Me.Controls.Add(Me.TblView)
    Me.Controls.Add(Me.tStrip)
    Me.Controls.Add(Me.sStrip)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.Name = "AutofillDlg"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Edit autofill entries"
    Me.sStrip.ResumeLayout(false)
    Me.sStrip.PerformLayout
    Me.tStrip.ResumeLayout(false)
    Me.tStrip.PerformLayout
    Me.ResumeLayout(false)
    Me.PerformLayout

End Sub
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents TblView As HTMLTable
    Friend WithEvents TxtFilter As TSInputBox
    Friend WithEvents BtnReveal As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents sStrip As StatusStripEx
    Friend WithEvents tStrip As ToolStripEx
End Class
