<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatePickerDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatePickerDlg))
        Me.DatePicker = New System.Windows.Forms.DateTimePicker()
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.lbCaption = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OptionLayout1 = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.sStrip.SuspendLayout()
        Me.OptionLayout1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DatePicker
        '
        Me.DatePicker.CalendarForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DatePicker.CalendarTitleForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.DatePicker.CustomFormat = "dd/MM/yyyy hh:mm"
        Me.DatePicker.Dock = System.Windows.Forms.DockStyle.Top
        Me.DatePicker.Location = New System.Drawing.Point(13, 13)
        Me.DatePicker.Name = "DatePicker"
        Me.DatePicker.Size = New System.Drawing.Size(258, 23)
        Me.DatePicker.TabIndex = 0
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbCaption, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 63)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(284, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 20
        '
        'lbCaption
        '
        Me.lbCaption.Name = "lbCaption"
        Me.lbCaption.Size = New System.Drawing.Size(129, 43)
        Me.lbCaption.Spring = True
        Me.lbCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.BtnSave.Size = New System.Drawing.Size(63, 28)
        Me.BtnSave.Text = "Select"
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
        'OptionLayout1
        '
        Me.OptionLayout1.AutoMargins = True
        Me.OptionLayout1.AutoSize = True
        Me.OptionLayout1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.OptionLayout1.ColumnCount = 1
        Me.OptionLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.OptionLayout1.Controls.Add(Me.DatePicker, 0, 0)
        Me.OptionLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionLayout1.Location = New System.Drawing.Point(0, 0)
        Me.OptionLayout1.Name = "OptionLayout1"
        Me.OptionLayout1.Padding = New System.Windows.Forms.Padding(10)
        Me.OptionLayout1.RowCount = 1
        Me.OptionLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptionLayout1.Size = New System.Drawing.Size(284, 49)
        Me.OptionLayout1.TabIndex = 21
        '
        'DatePickerDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(284, 111)
        Me.Controls.Add(Me.OptionLayout1)
        Me.Controls.Add(Me.sStrip)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DatePickerDlg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Date"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.OptionLayout1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents sStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents lbCaption As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents BtnSave As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnCancel As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents OptionLayout1 As OptionLayout
End Class
