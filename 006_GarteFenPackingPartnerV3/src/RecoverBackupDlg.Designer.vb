<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RecoverBackupDlg
    Inherits GarteFen.PackingPartnerV3.HelpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecoverBackupDlg))
        Me.TStrip = New GarteFen.PackingPartnerV3.ToolStripEx()
        Me.TxtFilter = New GarteFen.PackingPartnerV3.TSInputBox(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.BoxDay = New GarteFen.Extensions.TSComboBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnFolder = New System.Windows.Forms.ToolStripButton()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.LblMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnRestore = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TblFiles = New GarteFen.PackingPartnerV3.HTMLTable()
        Me.TStrip.SuspendLayout()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'TStrip
        '
        Me.TStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.TStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TxtFilter, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.BoxDay, Me.ToolStripSeparator2, Me.BtnFolder})
        Me.TStrip.Location = New System.Drawing.Point(0, 0)
        Me.TStrip.Name = "TStrip"
        Me.TStrip.Padding = New System.Windows.Forms.Padding(2)
        Me.TStrip.Size = New System.Drawing.Size(884, 35)
        Me.TStrip.Stretch = True
        Me.TStrip.TabIndex = 31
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
        Me.TxtFilter.Margin = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.TxtFilter.MinWidth = 150
        Me.TxtFilter.Name = "TxtFilter"
        Me.TxtFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.TxtFilter.Prompt = "Filter files"
        Me.TxtFilter.SelectOnFocus = True
        Me.TxtFilter.Size = New System.Drawing.Size(150, 26)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(28, 28)
        Me.ToolStripLabel2.Text = "Day"
        '
        'BoxDay
        '
        Me.BoxDay.AutoSize = False
        Me.BoxDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BoxDay.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxDay.Name = "BoxDay"
        Me.BoxDay.Padding = New System.Windows.Forms.Padding(2, 2, 5, 2)
        Me.BoxDay.SelectedIndex = -1
        Me.BoxDay.Size = New System.Drawing.Size(129, 26)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 31)
        '
        'BtnFolder
        '
        Me.BtnFolder.Image = CType(resources.GetObject("BtnFolder.Image"), System.Drawing.Image)
        Me.BtnFolder.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BtnFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnFolder.Name = "BtnFolder"
        Me.BtnFolder.Size = New System.Drawing.Size(111, 28)
        Me.BtnFolder.Text = "Choose Folder"
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LblMessage, Me.BtnRestore, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 513)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(884, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 34
        '
        'LblMessage
        '
        Me.LblMessage.Name = "LblMessage"
        Me.LblMessage.Size = New System.Drawing.Size(723, 43)
        Me.LblMessage.Spring = True
        Me.LblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnRestore
        '
        Me.BtnRestore.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnRestore.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnRestore.Image = CType(resources.GetObject("BtnRestore.Image"), System.Drawing.Image)
        Me.BtnRestore.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnRestore.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnRestore.Name = "BtnRestore"
        Me.BtnRestore.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnRestore.ShowDropDownArrow = False
        Me.BtnRestore.Size = New System.Drawing.Size(71, 28)
        Me.BtnRestore.Text = "Restore"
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
        'TblFiles
        '
        Me.TblFiles.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TblFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TblFiles.Location = New System.Drawing.Point(0, 35)
        Me.TblFiles.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TblFiles.Name = "TblFiles"
        Me.TblFiles.Size = New System.Drawing.Size(884, 478)
        Me.TblFiles.TabIndex = 33
        '
        'RecoverBackupDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.TblFiles)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecoverBackupDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Restore From Backup"
        Me.TStrip.ResumeLayout(False)
        Me.TStrip.PerformLayout()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtFilter As TSInputBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents BtnFolder As ToolStripButton
    Friend WithEvents BoxDay As Extensions.TSComboBox
    Friend WithEvents TblFiles As HTMLTable
    Friend WithEvents LblMessage As ToolStripStatusLabel
    Friend WithEvents BtnRestore As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents TStrip As ToolStripEx
    Friend WithEvents sStrip As StatusStripEx
End Class
