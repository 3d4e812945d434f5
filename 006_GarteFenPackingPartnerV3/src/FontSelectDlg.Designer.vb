<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FontSelectDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FontSelectDlg))
        Me.sStrip = New GarteFen.PackingPartnerV3.StatusStripEx()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnApply = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.OptFont = New GarteFen.PackingPartnerV3.OptionLayout()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbSample = New System.Windows.Forms.Label()
        Me.ColPicker = New GarteFen.PackingPartnerV3.ColourPicker()
        Me.chUline = New System.Windows.Forms.CheckBox()
        Me.cbSize = New System.Windows.Forms.ComboBox()
        Me.LblColors = New System.Windows.Forms.Label()
        Me.chBold = New System.Windows.Forms.CheckBox()
        Me.lbFonts = New System.Windows.Forms.ListBox()
        Me.chItalic = New System.Windows.Forms.CheckBox()
        Me.sStrip.SuspendLayout()
        Me.OptFont.SuspendLayout()
        Me.SuspendLayout()
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Dock = System.Windows.Forms.DockStyle.Top
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnApply, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(0, 241)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(544, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.Stretch = False
        Me.sStrip.TabIndex = 18
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(331, 43)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'BtnApply
        '
        Me.BtnApply.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BtnApply.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.BtnApply.Image = CType(resources.GetObject("BtnApply.Image"), System.Drawing.Image)
        Me.BtnApply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnApply.Margin = New System.Windows.Forms.Padding(2, 10, 2, 10)
        Me.BtnApply.Name = "BtnApply"
        Me.BtnApply.Padding = New System.Windows.Forms.Padding(10, 4, 10, 4)
        Me.BtnApply.ShowDropDownArrow = False
        Me.BtnApply.Size = New System.Drawing.Size(63, 28)
        Me.BtnApply.Text = "Apply"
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
        'OptFont
        '
        Me.OptFont.AutoMargins = False
        Me.OptFont.AutoSize = True
        Me.OptFont.ColumnCount = 3
        Me.OptFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.OptFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.OptFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.OptFont.Controls.Add(Me.Label1, 0, 0)
        Me.OptFont.Controls.Add(Me.Label2, 1, 0)
        Me.OptFont.Controls.Add(Me.lbSample, 0, 5)
        Me.OptFont.Controls.Add(Me.ColPicker, 2, 1)
        Me.OptFont.Controls.Add(Me.chUline, 1, 4)
        Me.OptFont.Controls.Add(Me.cbSize, 1, 1)
        Me.OptFont.Controls.Add(Me.LblColors, 2, 0)
        Me.OptFont.Controls.Add(Me.chBold, 1, 2)
        Me.OptFont.Controls.Add(Me.lbFonts, 0, 1)
        Me.OptFont.Controls.Add(Me.chItalic, 1, 3)
        Me.OptFont.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptFont.Location = New System.Drawing.Point(0, 0)
        Me.OptFont.Name = "OptFont"
        Me.OptFont.RowCount = 6
        Me.OptFont.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptFont.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptFont.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptFont.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptFont.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptFont.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.OptFont.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.OptFont.Size = New System.Drawing.Size(544, 241)
        Me.OptFont.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(4, 8, 8, 4)
        Me.Label1.Size = New System.Drawing.Size(224, 29)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Font"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(224, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(4, 8, 8, 4)
        Me.Label2.Size = New System.Drawing.Size(96, 29)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Style"
        Me.Label2.UseMnemonic = False
        '
        'lbSample
        '
        Me.lbSample.BackColor = System.Drawing.Color.White
        Me.OptFont.SetColumnSpan(Me.lbSample, 3)
        Me.lbSample.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbSample.Location = New System.Drawing.Point(8, 177)
        Me.lbSample.Margin = New System.Windows.Forms.Padding(8, 4, 8, 4)
        Me.lbSample.Name = "lbSample"
        Me.lbSample.Size = New System.Drawing.Size(528, 60)
        Me.lbSample.TabIndex = 12
        Me.lbSample.Text = "Sample Text"
        Me.lbSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ColPicker
        '
        Me.ColPicker.AutoSize = True
        Me.ColPicker.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ColPicker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ColPicker.Colour = System.Drawing.Color.Empty
        Me.ColPicker.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColPicker.Location = New System.Drawing.Point(328, 37)
        Me.ColPicker.Margin = New System.Windows.Forms.Padding(8)
        Me.ColPicker.Name = "ColPicker"
        Me.ColPicker.Padding = New System.Windows.Forms.Padding(4)
        Me.ColPicker.PastelColours = False
        Me.OptFont.SetRowSpan(Me.ColPicker, 4)
        Me.ColPicker.Size = New System.Drawing.Size(208, 128)
        Me.ColPicker.TabIndex = 16
        '
        'chUline
        '
        Me.chUline.AutoSize = True
        Me.chUline.Dock = System.Windows.Forms.DockStyle.Top
        Me.chUline.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chUline.Location = New System.Drawing.Point(228, 124)
        Me.chUline.Margin = New System.Windows.Forms.Padding(4)
        Me.chUline.Name = "chUline"
        Me.chUline.Size = New System.Drawing.Size(88, 21)
        Me.chUline.TabIndex = 5
        Me.chUline.Text = "Underline"
        Me.chUline.UseVisualStyleBackColor = True
        '
        'cbSize
        '
        Me.cbSize.Dock = System.Windows.Forms.DockStyle.Top
        Me.cbSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSize.FormattingEnabled = True
        Me.cbSize.Items.AddRange(New Object() {"6", "7", "8", "9", "10", "11", "12", "14", "16", "18", "20", "24", "30", "36", "40", "48", "60", "72"})
        Me.cbSize.Location = New System.Drawing.Point(228, 37)
        Me.cbSize.Margin = New System.Windows.Forms.Padding(4, 8, 4, 4)
        Me.cbSize.Name = "cbSize"
        Me.cbSize.Size = New System.Drawing.Size(88, 25)
        Me.cbSize.TabIndex = 10
        '
        'LblColors
        '
        Me.LblColors.AutoSize = True
        Me.LblColors.Dock = System.Windows.Forms.DockStyle.Top
        Me.LblColors.Location = New System.Drawing.Point(320, 0)
        Me.LblColors.Margin = New System.Windows.Forms.Padding(0)
        Me.LblColors.Name = "LblColors"
        Me.LblColors.Padding = New System.Windows.Forms.Padding(4, 8, 8, 4)
        Me.LblColors.Size = New System.Drawing.Size(224, 29)
        Me.LblColors.TabIndex = 15
        Me.LblColors.Text = "Colour"
        '
        'chBold
        '
        Me.chBold.AutoSize = True
        Me.chBold.Dock = System.Windows.Forms.DockStyle.Top
        Me.chBold.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chBold.Location = New System.Drawing.Point(228, 66)
        Me.chBold.Margin = New System.Windows.Forms.Padding(4)
        Me.chBold.Name = "chBold"
        Me.chBold.Size = New System.Drawing.Size(88, 21)
        Me.chBold.TabIndex = 3
        Me.chBold.Text = "Bold"
        Me.chBold.UseVisualStyleBackColor = True
        '
        'lbFonts
        '
        Me.lbFonts.BackColor = System.Drawing.Color.White
        Me.lbFonts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lbFonts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbFonts.FormattingEnabled = True
        Me.lbFonts.IntegralHeight = False
        Me.lbFonts.ItemHeight = 17
        Me.lbFonts.Location = New System.Drawing.Point(8, 37)
        Me.lbFonts.Margin = New System.Windows.Forms.Padding(8)
        Me.lbFonts.MinimumSize = New System.Drawing.Size(200, 0)
        Me.lbFonts.Name = "lbFonts"
        Me.OptFont.SetRowSpan(Me.lbFonts, 4)
        Me.lbFonts.Size = New System.Drawing.Size(208, 128)
        Me.lbFonts.TabIndex = 13
        '
        'chItalic
        '
        Me.chItalic.AutoSize = True
        Me.chItalic.Dock = System.Windows.Forms.DockStyle.Top
        Me.chItalic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chItalic.Location = New System.Drawing.Point(228, 95)
        Me.chItalic.Margin = New System.Windows.Forms.Padding(4)
        Me.chItalic.Name = "chItalic"
        Me.chItalic.Size = New System.Drawing.Size(88, 21)
        Me.chItalic.TabIndex = 4
        Me.chItalic.Text = "Italic"
        Me.chItalic.UseVisualStyleBackColor = True
        '
        'FontSelectDlg
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(544, 311)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.OptFont)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FontSelectDlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Font"
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.OptFont.ResumeLayout(False)
        Me.OptFont.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cbSize As ComboBox
    Friend WithEvents lbSample As Label
    Friend WithEvents lbFonts As ListBox
    Friend WithEvents LblColors As Label
    Friend WithEvents ColPicker As ColourPicker
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
    Friend WithEvents BtnApply As ToolStripDropDownButton
    Friend WithEvents OptFont As OptionLayout
    Friend WithEvents chUline As CheckBox
    Friend WithEvents chBold As CheckBox
    Friend WithEvents chItalic As CheckBox
    Friend WithEvents sStrip As StatusStripEx
End Class
