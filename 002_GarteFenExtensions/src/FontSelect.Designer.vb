<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FontSelect
    Inherits GarteFen.HelpViewer.HForm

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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btApply = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chBold = New System.Windows.Forms.CheckBox()
        Me.chItalic = New System.Windows.Forms.CheckBox()
        Me.chUline = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbSize = New System.Windows.Forms.ComboBox()
        Me.lbSample = New System.Windows.Forms.Label()
        Me.lbFonts = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cPicker = New GarteFen.Extensions.ColourPanel()
        Me.cbSize2 = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.btApply, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(220, 247)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(226, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'btApply
        '
        Me.btApply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btApply.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.btApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btApply.Location = New System.Drawing.Point(4, 3)
        Me.btApply.Name = "btApply"
        Me.btApply.Size = New System.Drawing.Size(67, 23)
        Me.btApply.TabIndex = 2
        Me.btApply.Text = "Apply"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Location = New System.Drawing.Point(154, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.FlatAppearance.BorderColor = System.Drawing.Color.DarkSlateGray
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Location = New System.Drawing.Point(79, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Font"
        '
        'chBold
        '
        Me.chBold.AutoSize = True
        Me.chBold.Location = New System.Drawing.Point(203, 58)
        Me.chBold.Name = "chBold"
        Me.chBold.Size = New System.Drawing.Size(50, 17)
        Me.chBold.TabIndex = 3
        Me.chBold.Text = "Bold"
        Me.chBold.UseVisualStyleBackColor = True
        '
        'chItalic
        '
        Me.chItalic.AutoSize = True
        Me.chItalic.Location = New System.Drawing.Point(203, 81)
        Me.chItalic.Name = "chItalic"
        Me.chItalic.Size = New System.Drawing.Size(50, 17)
        Me.chItalic.TabIndex = 4
        Me.chItalic.Text = "Italic"
        Me.chItalic.UseVisualStyleBackColor = True
        '
        'chUline
        '
        Me.chUline.AutoSize = True
        Me.chUline.Location = New System.Drawing.Point(203, 104)
        Me.chUline.Name = "chUline"
        Me.chUline.Size = New System.Drawing.Size(77, 17)
        Me.chUline.TabIndex = 5
        Me.chUline.Text = "Underline"
        Me.chUline.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(200, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Size"
        '
        'cbSize
        '
        Me.cbSize.FormattingEnabled = True
        Me.cbSize.Items.AddRange(New Object() {"6", "7", "8", "10", "11", "12", "14", "16", "18", "20", "24", "30", "36", "40", "48", "60", "72"})
        Me.cbSize.Location = New System.Drawing.Point(203, 25)
        Me.cbSize.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.cbSize.Name = "cbSize"
        Me.cbSize.Size = New System.Drawing.Size(71, 21)
        Me.cbSize.TabIndex = 10
        '
        'lbSample
        '
        Me.lbSample.BackColor = System.Drawing.Color.White
        Me.lbSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbSample.Location = New System.Drawing.Point(12, 152)
        Me.lbSample.Name = "lbSample"
        Me.lbSample.Size = New System.Drawing.Size(434, 83)
        Me.lbSample.TabIndex = 12
        Me.lbSample.Text = "Sample Text"
        Me.lbSample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbFonts
        '
        Me.lbFonts.BackColor = System.Drawing.Color.White
        Me.lbFonts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbFonts.FormattingEnabled = True
        Me.lbFonts.IntegralHeight = False
        Me.lbFonts.Location = New System.Drawing.Point(12, 25)
        Me.lbFonts.Name = "lbFonts"
        Me.lbFonts.Size = New System.Drawing.Size(185, 111)
        Me.lbFonts.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(280, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Colour"
        '
        'cPicker
        '
        Me.cPicker.AutoSize = True
        Me.cPicker.Colour = System.Drawing.Color.Empty
        Me.cPicker.Location = New System.Drawing.Point(283, 25)
        Me.cPicker.Name = "cPicker"
        Me.cPicker.Size = New System.Drawing.Size(166, 111)
        Me.cPicker.TabIndex = 16
        '
        'cbSize2
        '
        Me.cbSize2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSize2.FormattingEnabled = True
        Me.cbSize2.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7"})
        Me.cbSize2.Location = New System.Drawing.Point(203, 25)
        Me.cbSize2.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.cbSize2.Name = "cbSize2"
        Me.cbSize2.Size = New System.Drawing.Size(71, 21)
        Me.cbSize2.TabIndex = 17
        '
        'FontSelect
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(458, 288)
        Me.Controls.Add(Me.cPicker)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbFonts)
        Me.Controls.Add(Me.lbSample)
        Me.Controls.Add(Me.cbSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chUline)
        Me.Controls.Add(Me.chItalic)
        Me.Controls.Add(Me.chBold)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cbSize2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FontSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Font"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chBold As System.Windows.Forms.CheckBox
    Friend WithEvents chItalic As System.Windows.Forms.CheckBox
    Friend WithEvents chUline As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbSize As System.Windows.Forms.ComboBox
    Friend WithEvents lbSample As System.Windows.Forms.Label
    Friend WithEvents lbFonts As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btApply As System.Windows.Forms.Button
    Friend WithEvents cPicker As ColourPanel
    Friend WithEvents cbSize2 As System.Windows.Forms.ComboBox

End Class
