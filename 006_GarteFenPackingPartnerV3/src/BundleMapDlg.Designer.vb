<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BundleMapDlg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BundleMapDlg))
        Me.TableEx1 = New GarteFen.Extensions.TableEx()
        Me.cbSKU = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.udDeduct = New System.Windows.Forms.NumericUpDown()
        Me.sStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BtnSave = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BtnCancel = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TableEx1.SuspendLayout()
        CType(Me.udDeduct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableEx1
        '
        Me.TableEx1.AutoSize = True
        Me.TableEx1.ColumnCount = 2
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableEx1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableEx1.Controls.Add(Me.cbSKU, 0, 1)
        Me.TableEx1.Controls.Add(Me.Label4, 1, 0)
        Me.TableEx1.Controls.Add(Me.Label3, 0, 0)
        Me.TableEx1.Controls.Add(Me.udDeduct, 1, 1)
        Me.TableEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableEx1.Location = New System.Drawing.Point(5, 5)
        Me.TableEx1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TableEx1.Name = "TableEx1"
        Me.TableEx1.RowCount = 2
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableEx1.Size = New System.Drawing.Size(334, 60)
        Me.TableEx1.TabIndex = 0
        '
        'cbSKU
        '
        Me.cbSKU.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbSKU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbSKU.ForeColor = System.Drawing.Color.Black
        Me.cbSKU.FormattingEnabled = True
        Me.cbSKU.Location = New System.Drawing.Point(5, 31)
        Me.cbSKU.Margin = New System.Windows.Forms.Padding(5)
        Me.cbSKU.Name = "cbSKU"
        Me.cbSKU.Size = New System.Drawing.Size(264, 24)
        Me.cbSKU.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(279, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Deduct"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(5, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Product SKU"
        '
        'udDeduct
        '
        Me.udDeduct.AutoSize = True
        Me.udDeduct.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.udDeduct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.udDeduct.Location = New System.Drawing.Point(279, 31)
        Me.udDeduct.Margin = New System.Windows.Forms.Padding(5)
        Me.udDeduct.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.udDeduct.MinimumSize = New System.Drawing.Size(50, 0)
        Me.udDeduct.Name = "udDeduct"
        Me.udDeduct.Size = New System.Drawing.Size(50, 19)
        Me.udDeduct.TabIndex = 11
        Me.udDeduct.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'sStrip
        '
        Me.sStrip.BackColor = System.Drawing.Color.WhiteSmoke
        Me.sStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.BtnSave, Me.BtnCancel})
        Me.sStrip.Location = New System.Drawing.Point(5, 62)
        Me.sStrip.Name = "sStrip"
        Me.sStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.sStrip.Size = New System.Drawing.Size(334, 48)
        Me.sStrip.SizingGrip = False
        Me.sStrip.TabIndex = 17
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(157, 43)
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
        'BundleMapDlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(344, 115)
        Me.Controls.Add(Me.sStrip)
        Me.Controls.Add(Me.TableEx1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(360, 39)
        Me.Name = "BundleMapDlg"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Bundle Product"
        Me.TableEx1.ResumeLayout(False)
        Me.TableEx1.PerformLayout()
        CType(Me.udDeduct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sStrip.ResumeLayout(False)
        Me.sStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableEx1 As GarteFen.Extensions.TableEx
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents udDeduct As NumericUpDown
    Friend WithEvents cbSKU As ComboBox
    Friend WithEvents sStrip As StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents BtnSave As ToolStripDropDownButton
    Friend WithEvents BtnCancel As ToolStripDropDownButton
End Class
